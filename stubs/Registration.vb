' Stand-in for the licence server TORTERIO.RegUpdate. It always refuses: no key, setting or date
' makes it answer True.

Namespace TORTERIO.RegUpdate.Registration

  Public Class Registration

    Public Shared Function TORTERIO_isregistered(ByVal Product As String, ByVal ProductID As String, ByVal MajorVersion As String, ByVal FileDate As String, ByVal Flag1 As Boolean, ByVal Flag2 As Boolean, ByVal Key As String, ByVal Flag3 As Boolean) As Boolean
      Return False
    End Function

  End Class

End Namespace
