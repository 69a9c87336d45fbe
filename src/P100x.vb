''' <summary>
''' Declares the P100x.dll entry points used to start the driver and learn how many boards there
''' are, select a board, configure a channel, poll A/D values as raw Short or as Single, singly or
''' into a buffer, and close the driver, each returning a Short status.
''' </summary>
Module P100x
    Declare Function P100X_DriverInit Lib "P100x.dll" (ByRef wTotalBoards As Short) As Short
    Declare Function P100X_ActiveBoard Lib "P100x.dll" (ByVal wBoardNo As Short) As Short
    Declare Function P100X_SetChConfig Lib "P100x.dll" (ByVal wADChannel As Short, ByVal wConfig As Short) As Short
    Declare Function P100X_AdPollingH Lib "P100x.dll" (ByRef wADValue As Short) As Short
    Declare Function P100X_AdPollingF Lib "P100x.dll" (ByRef fADValue As Single) As Short
    Declare Function P100X_AdMultiPollingF Lib "P100x.dll" (ByRef fADBuf As Single, ByVal dwDataNo As Integer) As Short
    Declare Function P100X_DriverClose Lib "P100x.dll" () As Short
End Module
