' Wraps three entry points of a native library: the find and check calls turn any nonzero return
' code into True and zero into False, while the read call hands its integer result back unchanged,
' with zero meaning failure.
Imports Microsoft.Win32

Public Class PPPMANUtil
    Private Declare Function PPP_Find Lib "PPPMAN32.dll" () As Integer

    Private Declare Function PPP_Read Lib "PPPMAN32.dll" (ByVal wRKYAddress As Short, ByVal wHSPAddress As Short) As Integer

    Private Declare Function PPP_Check Lib "PPPMAN32.dll" (ByVal wRKYAddress As Short, ByVal wHSPAddress As Short, ByVal byMask As Byte) As Integer

    'Return true/false
    Public Shared Function PPP_FindX() As Boolean
        Dim tmpRC As Integer

        tmpRC = PPP_Find
        If tmpRC <> 0 Then
            PPP_FindX = True
        Else
            PPP_FindX = False
        End If
    End Function

    'Return the key value 0=fail
    Public Shared Function PPP_ReadX(ByVal tmpRKYAddress As Integer, ByVal tmpHSPAddress As Integer) As Integer
        Dim tmpRC As Integer

        ' The Integer addresses are narrowed to Short for the native call, so a value outside
        ' -32768 to 32767 raises an OverflowException here before the library is reached.
        tmpRC = PPP_Read(tmpRKYAddress, tmpHSPAddress)
        Return tmpRC
    End Function

    'Return the key value False/True
    Public Shared Function PPP_CheckX(ByVal tmpRKYAddress As Integer, ByVal tmpHSPAddress As Integer, ByVal tmpbyMask As Byte) As Boolean
        Dim tmpRC As Integer

        tmpRC = PPP_Check(tmpRKYAddress, tmpHSPAddress, tmpbyMask)
        If tmpRC <> 0 Then
            PPP_CheckX = True
        Else
            PPP_CheckX = False
        End If
    End Function
End Class
