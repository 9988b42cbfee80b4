' Shared helpers: a network-availability flag that raises an event when it changes, and big-endian
' encoding of integers and zero-terminated UTF-8 strings into byte arrays. The matching readers
' each consume bytes from the front of a List(Of Byte), so a buffer must be read in the same order
' it was written. It also has generic selection helpers and handlers that log settings changes and
' loads.
Option Explicit On
Option Strict On

Imports LanvoZo.ObtaTo.ObtaTo

Imports System.Configuration

Friend Module MdlFriend

    ''' <summary>
    ''' Starts True, so no event is raised until the value first becomes False.
    ''' </summary>
    Private mNetworkAvailable As Boolean = True
    Public Delegate Sub EvtNetworkAvailabilityChanged()
    Public Event NetworkAvailabilityChanged As EvtNetworkAvailabilityChanged

    ''' <summary>
    ''' Each member after Aucun is a distinct bit, so values can be combined with Or and tested with
    ''' And; ESound uses the same bits for the four shared kinds.
    ''' </summary>
    Public Enum EPopups
        Aucun = 0
        AddClient = 1
        RmvClient = 2
        Message = 4
        Ack = 8
    End Enum

    Public Enum ESound
        Aucun = 0
        AddClient = 1
        RmvClient = 2
        Message = 4
        Ack = 8
        Connect = 16
        Deconnect = 32
    End Enum

    Public Property NetworkAvailable() As Boolean
        Get
            Return mNetworkAvailable
        End Get
        Set(ByVal value As Boolean)
            ' Returning early on an unchanged value means the event fires only on a real change;
            ' the field is set before raising, so handlers read the new value.
            If mNetworkAvailable = value Then Exit Property
            mNetworkAvailable = value
            Try
                RaiseEvent NetworkAvailabilityChanged()
            Catch lEx As Exception
                ' Exceptions thrown by handlers are logged here and not passed to the caller of
                ' the setter.
                AddLog("MdlFriend.NetWorkAvailable", "Exception dans RaiseEvent : {0}", lEx, EPrio.Error)
            End Try
        End Set
    End Property

    Public Function GetByteArray(ByVal pData As Int32) As Byte()
        If pData < 0 Then
            ' Two's complement without an overflowing cast: adding 1 before Abs keeps
            ' Int32.MinValue in range. For -1, 0 is subtracted and the result is FFFFFFFF; for -2
            ' it is FFFFFFFE.
            Dim lValUInt32 As UInt32 = UInt32.MaxValue - CUInt(Math.Abs(pData + 1))
            Return GetByteArray(lValUInt32)
        End If

        Return GetByteArray(CType(pData, UInt32))
    End Function

    Public Function GetByteArray(ByVal pData As UInt32) As Byte()
        Dim lVal(3) As Byte

        ' Most significant byte first: 0x12345678 gives {12, 34, 56, 78}.
        lVal(3) = CByte(pData And &HFFUI)
        lVal(2) = CByte((pData And &HFF00UI) >> 8)
        lVal(1) = CByte((pData And &HFF0000UI) >> 16)
        lVal(0) = CByte((pData And &HFF000000UI) >> 24)

        Return lVal
    End Function

    Public Function GetByteArray(ByVal pData As String) As Byte()
        Dim lVal As New List(Of Byte)

        lVal.AddRange(Text.Encoding.UTF8.GetBytes(pData))

        ' A zero terminator is added unless the last byte is already zero, so an empty string
        ' encodes as {0}.
        If lVal.Count = 0 OrElse lVal(lVal.Count - 1) <> 0 Then
            lVal.Add(0)
        End If

        Return lVal.ToArray
    End Function

    Public Function GetByteArray(ByVal pData As Int16) As Byte()
        If pData < 0 Then
            ' Same mapping as the Int32 overload: -1 becomes FFFF, and -32768 becomes 8000.
            Dim lValUInt16 As UInt16 = CType(&HFFFFUI - CUShort(Math.Abs(pData + 1)), UInt16)
            Return GetByteArray(lValUInt16)
        End If

        Return GetByteArray(CType(pData, UInt16))
    End Function

    Public Function GetByteArray(ByVal pData As UInt16) As Byte()
        Dim lVal(1) As Byte

        lVal(1) = CByte(pData And &HFFUs)
        lVal(0) = CByte((pData And &HFF00Us) >> 8)

        Return lVal
    End Function

    Public Function GetInt32(ByVal pData As List(Of Byte)) As Int32
        Dim lVal32 As UInt32 = GetUInt32(pData)
        Dim lVal As Int32

        lVal = 0
        If lVal32 > Int32.MaxValue Then
            ' Reverses the encoding: FFFFFFFE gives -1 - 1 = -2, and 80000000 gives
            ' Int32.MinValue.
            lVal = CInt(-1 - (UInt32.MaxValue - lVal32))
        Else
            lVal = CType(lVal32, Int32)
        End If

        Return lVal
    End Function

    Public Function GetUInt32(ByVal pData As List(Of Byte)) As UInt32
        Dim lVal As UInt32

        ' The indexer throws if fewer than four bytes remain. The bytes are removed only after all
        ' four are read, so a failed read leaves the list intact.
        lVal = pData(0)
        lVal <<= 8
        lVal += pData(1)
        lVal <<= 8
        lVal += pData(2)
        lVal <<= 8
        lVal += pData(3)

        pData.RemoveRange(0, 4)

        Return lVal
    End Function

    Public Function GetString(ByVal pData As List(Of Byte)) As String
        Dim lStr As String = Nothing
        Dim i As Integer

        ' Stops at the first zero byte, then removes the decoded bytes together with the
        ' terminator.
        For i = 0 To pData.Count - 1
            If pData(i) = 0 Then
                lStr = Text.Encoding.UTF8.GetString(pData.GetRange(0, i).ToArray)
                pData.RemoveRange(0, i + 1)
                Exit For
            End If
        Next

        If lStr Is Nothing Then
            ' With no terminator, all remaining bytes are decoded and the list is emptied; an
            ' empty list gives an empty string.
            lStr = Text.Encoding.UTF8.GetString(pData.ToArray)
            pData.Clear()
        End If

        Return lStr
    End Function

    Public Function GetByteArray(ByVal pData As List(Of Byte), ByVal pNbByte As Integer, ByVal pAddData() As Byte) As Byte()
        Dim lRes As New List(Of Byte)
        lRes.AddRange(GetByteArray(pData, pNbByte))
        lRes.AddRange(pAddData)
        Return lRes.ToArray
    End Function

    Public Function GetByteArray(ByVal pData As List(Of Byte), ByVal pNbByte As Integer) As Byte()
        Dim lVal() As Byte

        ' Takes up to pNbByte bytes; a shorter list is returned whole and cleared, without
        ' throwing.
        If pData.Count >= pNbByte Then
            lVal = pData.GetRange(0, pNbByte).ToArray
            pData.RemoveRange(0, pNbByte)
        Else
            lVal = pData.GetRange(0, pData.Count).ToArray
            pData.Clear()
        End If

        Return lVal

    End Function

    Public Function GetShort(ByVal pData As List(Of Byte)) As Int16
        Dim lVal16 As UInt16 = GetUshort(pData)
        Dim lVal As Int16

        lVal = 0
        If lVal16 > &H7FFFs Then
            ' FFFF gives -1 - 0 = -1, and 8000 gives -32768.
            lVal = CType(-1 - (&HFFFFUs - lVal16), Int16)
        Else
            lVal = CType(lVal16, Int16)
        End If

        Return lVal
    End Function

    Public Function GetUshort(ByVal pData As List(Of Byte)) As UInt16
        Dim lVal As UInt16

        lVal = pData(0)
        lVal <<= 8
        lVal += pData(1)

        pData.RemoveRange(0, 2)

        Return lVal
    End Function

    Public Function GetByte(ByVal pTab As List(Of Byte)) As Byte
        Dim lVal As Byte

        lVal = pTab(0)
        pTab.RemoveAt(0)

        Return lVal
    End Function

    Public Function IIF(Of T)(ByVal pCond As Boolean, ByVal pValT As T, ByVal pValF As T) As T

        ' Both values are evaluated by the caller before the call, but the result stays typed as
        ' T.
        If pCond Then Return pValT Else Return pValF

    End Function

    Public Function Min(Of T As IComparable)(ByVal pValue1 As T, ByVal pValue2 As T) As T

        ' When the two values compare equal, the first argument is returned; Max does the same.
        If pValue1.CompareTo(pValue2) > 0 Then
            Return pValue2
        Else
            Return pValue1
        End If

    End Function

    Public Function Max(Of T As IComparable)(ByVal pValue1 As T, ByVal pValue2 As T) As T

        If pValue1.CompareTo(pValue2) < 0 Then
            Return pValue2
        Else
            Return pValue1
        End If

    End Function

    Friend Sub Setting_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs)

        ' Logs only when the new value differs from the current one, showing both.
        If My.Settings.Item(e.SettingName).Equals(e.NewValue) = False Then
            AddLog("Settings", "Paramètre ""{0}"" : Anc ""{1}"", New ""{2}""", e.SettingName, My.Settings.Item(e.SettingName), e.NewValue, EPrio.Information)
        End If

    End Sub

    Friend Sub Setting_SettingsLoaded(ByVal sender As Object, ByVal e As System.Configuration.SettingsLoadedEventArgs)

        ' Keyed by setting name, so the logged list is sorted alphabetically, one "Name (Type) :
        ' value" line per setting.
        Dim lSortedSetting As New SortedList(Of String, String)
        For Each lProp As SettingsProperty In My.Settings.Properties
            lSortedSetting.Add(lProp.Name, String.Format("{0} ({1}) : {2}", lProp.Name, My.Settings.Item(lProp.Name).GetType.ToString, My.Settings.Item(lProp.Name)))
        Next
        Dim lList As New List(Of String)
        lList.AddRange(lSortedSetting.Values)
        AddLog("Settings", "Settings : " & vbNewLine & " " & String.Join(vbNewLine & " ", lList.ToArray), EPrio.Information)

    End Sub
End Module
