''' <summary>
''' Declares no members, so it holds no state and no behaviour.
''' </summary>
Public Class ClsPPt

End Class
