''' <summary>
''' An empty class: it declares no members and holds no state.
''' </summary>
Public Class FDate

End Class
