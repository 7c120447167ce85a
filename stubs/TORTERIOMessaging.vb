' Stand-in for the maker's message library TORTERIO.TORTERIOTools.TORTERIOMessaging, which is
' not to be had. It keeps the messages of the session in a list with ascending IDs and shows them
' in a message box; only the members that the add-in calls are here.

Namespace TORTERIO.TORTERIOTools

  Public Module TORTERIOMessaging

    <Flags()> Public Enum MsgTypes As Integer
      All = 255
    End Enum

    Private Class Message
      Friend ID As Long
      Friend Text As String
      Friend Source As String
      Friend Ex As Exception
      Friend Type As MsgTypes
    End Class

    Private pMessages As New List(Of Message)

    ''' <summary>
    ''' Adds a message with the next ID. With ShowNow it is shown at once in a message box.
    ''' </summary>
    Public Sub MessageAdd(ByVal Text As String, ByVal Source As String, ByVal Ex As Exception, ByVal Type As MsgTypes, ByVal ShowNow As Boolean, ByVal Owner As IWin32Window)
      Dim objMsg As New Message With {.ID = MessagesLastID(MsgTypes.All) + 1, .Text = Text, .Source = Source, .Ex = Ex, .Type = Type}
      pMessages.Add(objMsg)
      If ShowNow Then showMessages({objMsg}, Owner)
    End Sub

    ''' <summary>
    ''' The ID of the last message of the given types, 0 while there is none.
    ''' </summary>
    Public Function MessagesLastID(ByVal Types As MsgTypes) As Long
      Dim objLast As Message = pMessages.LastOrDefault(Function(m) (m.Type And Types) <> 0)
      Return If(objLast Is Nothing, 0, objLast.ID)
    End Function

    ''' <summary>
    ''' Every message that the add-in adds reports a failure, so any message after LastID counts.
    ''' </summary>
    Public Function MessagesErrOccured(ByVal LastID As Long) As Boolean
      Return pMessages.Any(Function(m) m.ID > LastID)
    End Function

    ''' <summary>
    ''' Shows the messages after LastID of the given types in one message box. The two flags are
    ''' taken as the add-in passes them and change nothing here.
    ''' </summary>
    Public Sub MessagesShow(ByVal LastID As Long, ByVal Types As MsgTypes, ByVal Owner As IWin32Window, ByVal Flag1 As Boolean, ByVal Flag2 As Boolean)
      showMessages(pMessages.Where(Function(m) m.ID > LastID AndAlso (m.Type And Types) <> 0).ToArray, Owner)
    End Sub

    Private Sub showMessages(ByVal Messages() As Message, ByVal Owner As IWin32Window)
      If Messages.Length = 0 Then Exit Sub
      Dim strText As String = String.Join(vbCrLf & vbCrLf, Messages.Select(Function(m) m.Text & If(m.Ex Is Nothing, "", vbCrLf & m.Ex.Message)))
      MessageBox.Show(Owner, strText, Messages(0).Source, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

  End Module

End Namespace
