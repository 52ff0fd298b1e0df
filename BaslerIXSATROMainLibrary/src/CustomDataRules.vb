Imports System.Collections.Generic
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports Basler.Utilities.BinaryUtils
Imports Basler.Utilities.ZipTools

''' <summary>
''' Holds Visual IXSATROPlus custom data rules and functionality.
''' </summary>
Public Class CustomDataRules

#Region "CustomDataItem Structure"

    ''' <summary>
    ''' Defines a IXSATROPlus custom data item
    ''' </summary>
    Public Structure CustomDataItem
        ''' <summary>
        ''' One item is parsed from a "name;data" segment of the device text.
        ''' </summary>
        Dim SettingName As String
        Dim Data As String

    End Structure
#End Region

#Region "Member Variables"

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.CustomDataRules")
    Private ReadOnly _app As IApplication
    Private ReadOnly _protocol As BEProtocol
#End Region

    ''' <summary>
    ''' Creates an instance of the CustomDataRules class.
    ''' </summary>
    ''' <param name="app">Current Application object.</param>
    ''' <param name="protocol">Current Protocol object.</param>
    Public Sub New(ByVal app As IApplication, ByVal protocol As BEProtocol)
        _app = app
        _protocol = protocol

    End Sub

    ''' <summary>
    ''' Read IXSATROPlus® custom data from the device.
    ''' </summary>
    ''' <param name="statusView">Current status view.</param>
    ''' <param name="customData">List of CustomDataItem to populate with data from the device.</param>
    ''' <returns>true if successful</returns>
    Public Function ReadCustomData(ByVal statusView As Utilities.IStatusView, ByVal customData As List(Of CustomDataItem)) As Boolean
        Dim retVal As Boolean = True


        Try

            Dim fileData As Byte() = Nothing
            Dim title As String = MLString.ml_string(4829, "Reading IXSATROPlus® Custom Data")

            Dim args As DeviceLibrary.RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(Nothing, False)

            If _protocol.ReadFile(args, "10", fileData, False, 10000, title, "*EMPTY*", statusView, Nothing, True) Then

                ' The device file is compressed and is read back as ASCII text after
                ' decompression.
                Dim customDataText As String = ByteArrayToAscii(DecompressByteArray(fileData))

                ' Text starting with "DEFAULT" means no custom data was ever stored. The list is
                ' left as it is and True is returned.
                If customDataText.StartsWith("DEFAULT") Then
                    'Customer Data was never populated
                Else
                    Dim items As List(Of CustomDataItem) = GenerateCustomData(customDataText)
                    If items IsNot Nothing Then
                        customData.Clear()
                        customData.AddRange(items)
                    End If
                End If
            Else
                retVal = False
            End If

        Catch ex As Exception
            ' Any exception gives False, and nothing is logged here.
            retVal = False
        End Try



        Return retVal
    End Function

    ''' <summary>
    ''' Writes IXSATROPlus® custom data to the device.
    ''' </summary>
    ''' <param name="statusView">Current status object.</param>
    ''' <param name="data">Array of Bytes to be written.</param>
    ''' <returns>true if successful</returns>
    Public Function WriteCustomData(ByVal statusView As Utilities.IStatusView, ByVal data As Byte()) As Boolean
        Dim retVal As Boolean = True

        Try
            ' Above 4000 bytes only the log wording changes. The limit that stops the send is the
            ' 8000 check below.
            If data.Length > 4000 Then
                log.VerboseFormat("IXSATROPlus custom data size > 50% of max size.  Current size is {0}.", _
                                  data.Length.ToString())
            Else
                log.VerboseFormat("IXSATROPlus custom data current size is {0}", _
                                  data.Length.ToString())
            End If

            ' 8000 bytes or more is refused without contacting the device and returns False. Null
            ' data throws and is caught as False.
            If data.Length < 8000 Then

                Dim args As DeviceLibrary.RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(Nothing, False)
                Dim title As String = MLString.ml_string(4821, "Sending IXSATROPlus® Custom Data")
                If Not _protocol.SendFile(args, "10", data, False, 10000, title, "*EMPTY*", statusView, Nothing, False, False) Then
                    retVal = False
                End If
            Else
                log.WarnFormat("ERROR - IXSATROPlus custom data size is to big. ({0})", data.Length.ToString())

                retVal = False
            End If

        Catch ex As Exception
            retVal = False
        End Try


        Return retVal
    End Function

    ''' <summary>
    ''' Convert a string into a list of CustomDataItems.
    ''' </summary>
    Private Shared Function GenerateCustomData(ByVal customData As String) As List(Of CustomDataItem)
        ' Items are separated by '|' and name from data by ';'. Example: "A;1|B;2" gives two
        ' items, (A, "1") and (B, "2"). Text after a second ';' is ignored.
        Dim returnList As New List(Of CustomDataItem)

        Try
            Dim customDataArray As String() = customData.Split("|"c)

            For Each cdi As String In customDataArray
                Dim dataArray As String() = cdi.Split(";"c)

                Dim tmpItem As New CustomDataItem
                tmpItem.SettingName = dataArray(0)
                tmpItem.Data = dataArray(1)

                returnList.Add(tmpItem)
            Next

        Catch ex As Exception
            ' A segment without ';', such as one left by a trailing '|', throws. The whole result
            ' then becomes Nothing rather than a partial list.
            returnList = Nothing

        End Try



        Return returnList
    End Function


End Class
