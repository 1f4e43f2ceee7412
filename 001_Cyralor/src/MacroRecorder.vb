''' <summary>
''' Collects window messages between StartRecording and StopRecording. StartRecording starts a new
''' list and sets the flag that lets AddKeyStroke append to it. StopRecording clears the flag and
''' wraps the list in a new Macro held in RecordedMacro. SaveMacro reads that macro through the
''' shared ActiveRecorder.
''' </summary>
Public Class MacroRecorder
#Region "Constructors & Init"
  Public Sub New()
  End Sub
#End Region

#Region "Declarations"
  Property RecordedMacro As Cyralor.Macro
  Private _DoRecordMacro As Boolean = False
  Public NewRecordedMacro As Macro
  Private NewMacroKeys As New List(Of Message)
  Public Shared Property ActiveRecorder As MacroRecorder
#End Region

#Region "Properties"
  Public ReadOnly Property DoRecordMacro() As Boolean
    Get
      Return _DoRecordMacro
    End Get
  End Property
#End Region

#Region "Methods"
  Public Sub StartRecording()
    NewMacroKeys = New List(Of Message)
    _DoRecordMacro = True
  End Sub
  Public Sub AddKeyStroke(ByVal KeyMessage As Message)
    If DoRecordMacro = True Then
      NewMacroKeys.Add(KeyMessage)
    End If
  End Sub
  Public Sub StopRecording()
    _DoRecordMacro = False
    Dim _NewMacro As New Macro(New List(Of Message), "")
    ' The list is assigned, not copied; StartRecording and Reset later replace NewMacroKeys with a
    ' new list, leaving the stored macro intact.
    _NewMacro.KeyMessages = NewMacroKeys
    RecordedMacro = _NewMacro
  End Sub
  Public Sub Reset()
    NewMacroKeys = New List(Of Message)
    NewRecordedMacro = Nothing
  End Sub

  Public Sub SaveRecordedMacro()
    Dim f As New SaveMacro
    f.ShowDialog()
    f.Dispose()
  End Sub
#End Region

End Class
