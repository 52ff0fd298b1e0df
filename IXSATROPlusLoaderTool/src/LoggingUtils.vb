' Sets up the TracerX binary log file and writes the culture and number-format settings into it.
' InitLogging must run before ProgramStandardData and before any logger writes; the Domain
' constructor calls them in that order.
Imports Basler

Class LoggingUtils

    ''' <summary>
    ''' Initialize and configure logging
    ''' </summary>
    Public Shared Sub InitLogging()
        ' Initialize logging configuration.
        TracerX.Logger.Xml.Configure("LoggerConfig.xml")
        TracerX.Logger.DefaultBinaryFile.Name = "IXSATROPlusLoader_Log"
        ' The log file is capped at 10 MB, and circular logging starts once 2 KB have been
        ' written, with no delay.
        TracerX.Logger.DefaultBinaryFile.MaxSizeMb = 10
        TracerX.Logger.DefaultBinaryFile.CircularStartSizeKb = 2
        TracerX.Logger.DefaultBinaryFile.CircularStartDelaySeconds = 0

        ' The file is opened only after every property has been set, so the size and circular
        ' settings apply to it.
        TracerX.Logger.DefaultBinaryFile.Open()
    End Sub

    Public Shared Sub ProgramStandardData()
        With TracerX.Logger.StandardData
            Using .InfoCall
                .Info("Thread.CurrentThread.CurrentCulture = ", Threading.Thread.CurrentThread.CurrentCulture)
                .Info("Thread.CurrentThread.CurrentUICulture = ", Threading.Thread.CurrentThread.CurrentUICulture)
                Dim decimalSeparator As String = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
                ' A bare "." or "," is easy to misread in the log, so the common separators are
                ' also logged by name.
                If decimalSeparator = "." Then
                    .Info("NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = Period (", decimalSeparator, ")")
                ElseIf decimalSeparator = "," Then
                    .Info("NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = Comma (", decimalSeparator, ")")
                Else
                    .Info("NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = ", decimalSeparator)
                End If
            End Using
        End With
    End Sub

End Class
