''' <summary>
''' User control holding one flat Button1 whose colours are set in InitializeComponent.
''' </summary>
Public Class TransparentButton
    Private _isEnabled As Boolean

    Private Sub TransparentButton_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Only stores the flag; nothing in this class applies it to Button1.
    ''' </summary>
    Public Property IsEnabled() As Boolean
        Get
            Return _isEnabled
        End Get
        Set(ByVal value As Boolean)
            _isEnabled = value
        End Set
    End Property
End Class
