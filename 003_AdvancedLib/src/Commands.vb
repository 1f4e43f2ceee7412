''' <summary>
''' FTP verbs; ToString gives the verb as it is sent.
''' </summary>
Public Enum Commands
    USER
    PASS
    NOOP
    PWD
    CWD
    MKD
    RMD
    DELE
    RNFR
    RNTO
    SITE
    FEAT
    PASV
    TYPE
    SIZE
    RETR
    STOR
    STOU
    LIST
    QUIT
End Enum
