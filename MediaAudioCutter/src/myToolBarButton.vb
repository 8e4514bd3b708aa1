''' <summary>
''' A toolbar button that stands for a menu item (and, for Mark start and Mark end, the form's
''' Mark button). Its Enabled state is passed on to both, so they are on and off together.
''' </summary>
Public Class myToolBarButton
    Inherits System.Windows.Forms.ToolBarButton

    Public Property MenuItem As System.Windows.Forms.MenuItem

    Public Property Button As System.Windows.Forms.Button

    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
            If Not MenuItem Is Nothing Then
                MenuItem.Enabled = Value
            End If
            If Not Button Is Nothing Then
                Button.Enabled = Value
            End If
        End Set
    End Property
End Class
