''' <summary>
''' This program's side of the add-in stop flag. Form1.stopFlag writes it (through the delegate
''' the add-in's own Std calls) and StdFunc.WaitMilliSec ends its wait when it is set.
''' </summary>
Public Class Std
    Public Shared e___StopFlag As Boolean
End Class
