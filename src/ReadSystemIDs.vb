' Reads hardware identifiers through WMI: each function runs a SelectQuery on one WMI class and
' returns one property of the result as a string.
Imports System.Management
Module ReadSystemIDs
    Public Function GetProcessorId() As String

        Dim mbo As ManagementObject
        Dim query As SelectQuery
        Dim mbs As ManagementObjectSearcher
        Dim strTemp As String

        'Win32_processor class
        query = New SelectQuery("Win32_processor")
        mbs = New ManagementObjectSearcher(query)

        strTemp = ""

        ' Each pass overwrites strTemp, so with several processors the last one enumerated wins;
        ' with none, the empty string set above is returned.
        For Each mbo In mbs.Get
            strTemp = mbo("processorId").ToString
        Next

        Return strTemp

    End Function
    Public Function GetMotherBoardID() As String


        Dim mbo As ManagementObject
        Dim query As SelectQuery
        Dim mbs As ManagementObjectSearcher
        Dim strTemp As String

        query = New SelectQuery("Win32_BaseBoard")
        mbs = New ManagementObjectSearcher(query)

        strTemp = ""

        ' Same last-instance-wins loop as GetProcessorId, here reading the baseboard's
        ' SerialNumber.
        For Each mbo In mbs.Get
            strTemp = mbo("SerialNumber").ToString
        Next

        Return strTemp

    End Function

End Module
