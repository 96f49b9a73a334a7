' Stand-in for Windows Management Instrumentation (System.Management), which these machines lack.
' It serves only Win32_Processor.ProcessorId, read from /proc/cpuinfo, one object per processor.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.IO

Namespace System.Management

    Public Class ManagementClass
        Private mPath As String

        Public Sub New(ByVal path As String)
            mPath = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim result As New ManagementObjectCollection
            If mPath <> "Win32_Processor" Then Return result
            For Each block As String In File.ReadAllText("/proc/cpuinfo").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim fields As New Dictionary(Of String, String)
                For Each line As String In block.Split(New Char() {ControlChars.Lf})
                    Dim colon As Integer = line.IndexOf(":"c)
                    If colon > 0 Then fields(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
                Next
                If fields.ContainsKey("processor") Then
                    Dim processor As New ManagementObject
                    processor.Properties("ProcessorId") = New PropertyData(ProcessorId(fields))
                    result.Add(processor)
                End If
            Next
            Return result
        End Function

        ' The CPUID.1 EDX bits, lowest first, under the names that /proc/cpuinfo gives them.
        Private Shared ReadOnly EdxFlags As String() = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep", "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}

        ''' <summary>
        ''' As Windows lays it out on x86: the feature word, then the signature, 8 hex digits each.
        ''' Elsewhere the signature is the main ID register built from implementer, variant, part
        ''' and revision, after a zero feature word.
        ''' </summary>
        Private Shared Function ProcessorId(ByVal fields As Dictionary(Of String, String)) As String
            Dim features As UInteger = 0
            Dim signature As UInteger
            If fields.ContainsKey("cpu family") Then
                Dim flags As New List(Of String)(Field(fields, "flags").Split(" "c))
                For bit As Integer = 0 To 31
                    If EdxFlags(bit) <> "" AndAlso flags.Contains(EdxFlags(bit)) Then features = features Or (1UI << bit)
                Next
                Dim family As UInteger = Number(fields, "cpu family")
                Dim model As UInteger = Number(fields, "model")
                Dim baseFamily As UInteger = Math.Min(family, 15UI)
                Dim extModel As UInteger = If(family >= 6, model >> 4, 0UI)
                signature = ((family - baseFamily) << 20) Or (extModel << 16) Or (baseFamily << 8) Or ((model And 15UI) << 4) Or Number(fields, "stepping")
            Else
                signature = (Number(fields, "CPU implementer") << 24) Or (Number(fields, "CPU variant") << 20) Or (15UI << 16) Or (Number(fields, "CPU part") << 4) Or Number(fields, "CPU revision")
            End If
            Return features.ToString("X8") & signature.ToString("X8")
        End Function

        Private Shared Function Field(ByVal fields As Dictionary(Of String, String), ByVal name As String) As String
            If fields.ContainsKey(name) Then Return fields(name)
            Return ""
        End Function

        ' Decimal, or hex with a 0x prefix, as /proc/cpuinfo writes them; 0 where missing.
        Private Shared Function Number(ByVal fields As Dictionary(Of String, String), ByVal name As String) As UInteger
            Dim text As String = Field(fields, name)
            If text.StartsWith("0x") Then Return Convert.ToUInt32(text.Substring(2), 16)
            Dim value As UInteger
            UInteger.TryParse(text, value)
            Return value
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits Collection(Of ManagementObject)
    End Class

    Public Class ManagementObject
        Public ReadOnly Properties As New Dictionary(Of String, PropertyData)
    End Class

    Public Class PropertyData
        Public ReadOnly Value As Object

        Public Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
    End Class
End Namespace
