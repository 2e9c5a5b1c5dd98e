' Declares three IME usage choices: none, plain use, or use with TSF.
Namespace Controls
    Public Enum ImeModeUsage
        NoUse
        Use
        UseWithTSF
    End Enum
End Namespace
