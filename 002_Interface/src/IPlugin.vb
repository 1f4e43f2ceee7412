Public Interface IPlugin
    Sub Main()
    Sub Started()
    Sub Closing()

    ReadOnly Property MetaInformation() As Copyright
End Interface
