''' <summary>
''' Pairs a display text with an array of Action delegates; ToString returns that text, so a list or
''' combo control that shows items through ToString displays the text while the delegates travel
''' with the item.
''' </summary>
Public Class ComboAction
    Private ReadOnly _text As String
    Private ReadOnly _action As Action()

    Public Sub New(ByVal text As String, ByVal action As Action())
        _text = text
        _action = action
    End Sub
    Public ReadOnly Property Text() As String
        Get
            Return _text
        End Get
    End Property
    Public ReadOnly Property Action() As Action()
        Get
            Return _action
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
