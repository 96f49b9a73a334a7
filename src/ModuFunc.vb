' Reads the processor ID through WMI, passes it to MD55.Encrypt and compares the result with a
' registration value stored under HKLM. It also reads and writes per-user settings under HKCU.
' GetRegNo depends on GetCpu; the settings helpers stand alone.
Imports System
Imports Microsoft.Win32
Imports System.Management
Module ModuFunc
    Public REGNO As String
    Public Function GetCpu() As String
        Dim mcpu As New Management.ManagementClass("Win32_Processor")
        Dim mcol As Management.ManagementObjectCollection
        Dim minst As Management.ManagementObject
        mcol = mcpu.GetInstances()
        ' With no processor instances the result stays empty; with several, the last one read
        ' wins.
        GetCpu = ""
        For Each minst In mcol
            GetCpu = minst.Properties("ProcessorId").Value.ToString
            ' 从返回的集合中取出一项，提取它的ProcessorId属性值
        Next

    End Function
    Public Function GetRegNo() As String

        '取序列号任 再取寄存器保存内容
        '比较返回
        Dim sCpu As String = GetCpu()
        Dim sRegNo As String
        Dim sKey As String
        Try
            ' The expected key is derived from the CPU ID with "x" appended.
            sKey = MD55.Encrypt(sCpu + "x", 16)

            sRegNo = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ralvirel", "vellelor_regno", "")
        Catch ex As Exception
            sRegNo = ""
            ' On failure the mismatched "" and "1" force an empty result.
            sKey = "1"
        End Try

        If sRegNo = sKey Then
            GetRegNo = sRegNo
        Else
            GetRegNo = ""
        End If

    End Function
    Public Sub OpenUrl(ByVal sUrl As String)
        Process.Start("IEXPLORE.EXE", sUrl)
    End Sub

    Public Sub SaveSettings(ByVal skey As String, ByVal sValue As String)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\RalviRel", skey, sValue)
    End Sub
    Public Function GetSettingsA(ByVal skey As String, ByVal DefVal As String) As String

		' Registry key names are case-insensitive, so this reads the key SaveSettings writes.
		GetSettingsA = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\ralvirel", skey, DefVal)
	End Function

End Module
