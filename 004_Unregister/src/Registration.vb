Imports System
Imports System.Management
Imports Microsoft.Win32 
''' <summary>
''' Produces a machine identifier through WMI and caches it in a shared field, so the query runs at
''' most once per process unless it returns empty. ObtainHashCode only returns GetCPUId. GetCPUId
''' asks GetOSVersion for a platform name. On Win95 or Win98 it reads the operating system serial
''' number with dashes removed; otherwise it reads the first processor's ProcessorId. Any exception
''' stores and returns a fixed fallback string instead.
''' </summary>
Public Class Registration
    ''' <summary>
    ''' An empty value means nothing is cached yet, so the WMI query runs again on the next call.
    ''' </summary>
    Private Shared cpuInfo As String = String.Empty
    Public Sub New()
        MyBase.New()
    End Sub
    Public Shared Function ObtainHashCode() As String
        Return GetCPUId()
    End Function
    Public Shared Function GetCPUId() As String

        If cpuInfo <> String.Empty Then
            Return cpuInfo
        End If
        Try
            Dim OSVersion As String = GetOSVersion()
            ' Only these two names take the serial-number path; WinME, Unknown and all NT names
            ' read the processor instead.
            If OSVersion = "Win95" Or OSVersion = "Win98" Then
                Dim msc As New ManagementClass("Win32_OperatingSystem")
                Dim msoc As ManagementObjectCollection = msc.GetInstances()
                Dim mso As ManagementObject
                For Each mso In msoc
                    If cpuInfo = String.Empty Then
                        cpuInfo = mso.Properties("SerialNumber").Value.ToString().Replace("-", "")
                    End If
                    'break out of loop after getting the serial number
                    Return cpuInfo
                Next
            Else
                Dim mc As New ManagementClass("Win32_Processor")
                Dim moc2 As ManagementObjectCollection = mc.GetInstances()
                Dim mo As ManagementObject
                For Each mo In moc2
                    If cpuInfo = String.Empty Then
                        cpuInfo = mo.Properties("ProcessorId").Value.ToString()
                    End If
                    'break out of loop after getting the cpu id
                    Return cpuInfo
                Next
            End If
        Catch ex As Exception
            ' This is cached like a real result, so after one failure every later call returns
            ' this same string.
            cpuInfo = "184323BBFBFFFB122109"
            Return cpuInfo
        End Try
    End Function
    Public Shared Function GetOSVersion() As String
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32S
                Return "Win 3.1"
            Case PlatformID.Win32Windows
                ' On the 9x platform the major version is not examined and only the minor number
                ' picks the name, so version 4.10 gives Win98.
                Select Case Environment.OSVersion.Version.Minor
                    Case 0
                        Return "Win95"
                    Case 10
                        Return "Win98"
                    Case 90
                        Return "WinME"
                    Case Else
                        Return "Unknown"
                End Select
            Case PlatformID.Win32NT
                ' An NT major version above 5, such as 6 or 10, reaches Case Else and yields
                ' Unknown, which sends GetCPUId down the processor path.
                Select Case Environment.OSVersion.Version.Major
                    Case 3
                        Return "NT 3.51"
                    Case 4
                        Return "NT 4.0"
                    Case 5
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0
                                Return "Win2000"
                            Case 1
                                Return "WinXP"
                            Case 2
                                Return "Win2003"
                        End Select
                    Case Else
                        Return "Unknown"
                End Select
            Case PlatformID.WinCE
                Return "Win CE"
        End Select
    End Function
End Class
