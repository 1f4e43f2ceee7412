' Replays recorded window messages into the main form's editor. PlayMacroMultipleTimes joins Count
' copies of a macro's KeyMessages into one shared macro and sets the MacroIsPlaying flag. It then
' hands that list through a delegate to SendMacroMessages, which passes each message to
' SendMessage. SendMessage calls the target control's non-public WndProc through reflection.
' PlayMacro is the case where Count is 1.
Imports System.Runtime.InteropServices
Imports System.Threading

'''-----------------------------------------------------------------------------------------------------------------
''' <summary>
''' Class MacroPlayer.
''' </summary>
''' <remarks></remarks>
'''-----------------------------------------------------------------------------------------------------------------
Public Class MacroPlayer
#Region "Constructors & Init"
#End Region
#Region "Declarations"
  Private Shared _MacroIsPlaying As Boolean
  ''' <summary>
  ''' Managed stand-in for user32's SendMessage: hands the message to the WndProc of the control
  ''' that owns hWnd and returns its result.
  ''' </summary>
  Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal uMsg As Integer, _
   ByVal wParam As Integer, ByVal lParam As Integer) _
    As Integer
    ' The Message sits in an array because WndProc takes it ByRef, and reflection writes the
    ' updated value back into args(0), which is where the result is read from.
    Dim args As Object() = {Message.Create(hWnd, uMsg, New IntPtr(wParam), New IntPtr(lParam))}
    GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Control.FromHandle(hWnd), args)
    Return CType(args(0), Message).Result.ToInt32()
  End Function
#End Region

#Region "Properties"
  Public Shared ReadOnly Property MacroIsPlaying() As Boolean
    Get
      Return _MacroIsPlaying
    End Get
  End Property
#End Region

#Region "Methods"
  Public Shared Sub PlayMacro(ByVal Source As Macro)
    PlayMacroMultipleTimes(Source, 1)
  End Sub
  Private Shared MacroMultiTimeMacro As New Macro(Nothing, "")

  Delegate Sub SendMacroMultiTimeMacro(ByVal MacroMultiTimeMacro As Macro)
  Public Shared Sub PlayMacroMultipleTimes(ByVal Source As Macro, ByVal Count As Integer)
    ' A fresh list is built on each call, so copies never pile up across calls; for example, Count
    ' 3 over messages A,B yields A,B,A,B,A,B, and a Count below 1 yields no messages.
    MacroMultiTimeMacro = New Macro(New List(Of Message), "")
    _MacroIsPlaying = True

    Try
      For I As Integer = 1 To Count
        For iL As Integer = 0 To Source.KeyMessages.Count - 1
          MacroMultiTimeMacro.KeyMessages.Add(Source.KeyMessages.Item(iL))
        Next
      Next
      Dim MTMController As New SendMacroMultiTimeMacro(AddressOf SendMacroMessages)
      ' Invoke runs synchronously on the calling thread, so MacroIsPlaying stays True until every
      ' message has been sent.
      MTMController.Invoke(MacroMultiTimeMacro)
      _MacroIsPlaying = False
      Exit Sub
    Catch ex As Exception
      ' Clears the flag after any failure so MacroIsPlaying does not stay True; the exception is
      ' not rethrown.
      _MacroIsPlaying = False
    End Try
  End Sub
  Private Shared Sub SendMacroMessages(ByVal _MacroMultiTimeMacro As Macro)
    For Each KeyMessage As Message In _MacroMultiTimeMacro.KeyMessages
      SendMessage(MainFrm.Editor.Handle, KeyMessage.Msg, CInt(KeyMessage.WParam), CInt(KeyMessage.LParam))
    Next
  End Sub
#End Region
End Class
