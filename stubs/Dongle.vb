' Stand-in for the licence dongle, which can't be had here: it always refuses, so the program runs
' unauthorised (trial) and its trial limits stay in force.
Public Module 加密狗
    Public Function 已授权() As Boolean
        Return False
    End Function
End Module
