Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuNetworkUpload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tBtTimer As System.Windows.Forms.Timer
End Class
