''' <summary>
''' What a transfer was, as the transfer log (tblBTLogRS.StatusID) stores it beside eBTStatus's
''' Receiving (3) and Sending (4): a lottery prize sent to a winner.
''' </summary>
Public Enum SendingFileType
    Lottary = 7
End Enum
