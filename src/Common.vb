' Static helpers shared across the program: the program's folder, its version parts, and a build
' date decoded from the revision number; date formatting, path tidying and byte-size text; drawing
' text into a small icon; appending timestamped lines to a log file; and a one-time settings
' upgrade. Each member stands alone and keeps no state, apart from the files and settings it
' touches. ProgPath relies on ProperPath, so the folder it returns always ends in the directory
' separator.
Imports System.IO
Imports System.Drawing.Drawing2D

Public Class Common

    Public Shared ReadOnly Property ProgPath() As String
        Get
            Return ProperPath(My.Application.Info.DirectoryPath)
        End Get
    End Property

    ''' <summary>
    ''' With bolShortVersion only "Major.Minor" is returned; otherwise the full four-part version
    ''' string.
    ''' </summary>
    Public Shared ReadOnly Property ProgVersion(Optional ByVal bolShortVersion As Boolean = False) As String
        Get
            If bolShortVersion = True Then
                Return My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString
            Else
                Return My.Application.Info.Version.ToString
            End If

        End Get
    End Property

    Public Shared ReadOnly Property ProgBuild() As Int32
        Get
            Return My.Application.Info.Version.Build
        End Get
    End Property

    Public Shared ReadOnly Property ProgBuildDate() As Date
        Get
            ' The revision is read as two year digits followed by a day-of-year, so it needs at
            ' least three digits. For revision 24123, "24" becomes the year and the day is 123, so
            ' 122 days are added to the first of January.
            Dim strRev As String = My.Application.Info.Version.Revision.ToString
            Dim strYear As String = Left(strRev, 2)
            Dim strBDay As String = Mid(strRev, 3, Len(strRev) - 2)

            ' How the two-digit year maps to a century is left to CDate and the current culture;
            ' the day and month are both 01, so day-month order does not matter.
            Dim dateYear As Date = CDate("01/01/" & strYear)

            Return dateYear.AddDays(CDbl(strBDay) - 1)
        End Get

    End Property

    Public Shared Function MediumDate(ByVal theDate As Date, Optional ByVal dateSeperator As String = "-") As String
        Dim strFormatter As String
        Try
            ' The separator goes into the format string as is, so a "/" there becomes the
            ' culture's date separator and letters are read as format codes. The default gives a
            ' pattern like dd-MMM-yyyy.
            strFormatter = "dd" & dateSeperator & "MMM" & dateSeperator & "yyyy"
            MediumDate = Format(theDate, strFormatter)
        Catch ex As Exception
            MediumDate = "Error"
        End Try
    End Function

    Public Shared Function usDate(ByVal theDate As Date, Optional ByVal dateSeperator As String = "/") As String
        Dim strFormatter As String
        Dim strResults As String
        Try
            strFormatter = "MM" & dateSeperator & "dd" & dateSeperator & "yyyy"
            strResults = Format(theDate, strFormatter)
        Catch ex As Exception
            strResults = "Error"
        End Try
        Return strResults
    End Function

    Public Shared Function ukDate(ByVal theDate As Date, Optional ByVal dateSeperator As String = "/") As String
        Dim strFormatter As String
        Dim strResults As String
        Try
            strFormatter = "dd" & dateSeperator & "MM" & dateSeperator & "yyyy"
            strResults = Format(theDate, strFormatter)
        Catch ex As Exception
            strResults = "Error"
        End Try
        Return strResults
    End Function
    Public Shared Function getFolderFromFullFilePath(ByVal strFullFilePath As String) As String
        Try
            ' The folder keeps its trailing separator (IO.Path.DirectorySeparatorChar). A path with no
            ' separator gives "".
            getFolderFromFullFilePath = Mid(strFullFilePath, 1, InStrRev(strFullFilePath, IO.Path.DirectorySeparatorChar))
        Catch ex As Exception
            getFolderFromFullFilePath = ""
        End Try

    End Function

    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    Public Shared Function CreateTextIcon(ByVal Text As String, ByVal Font As Font, ByVal Colour As Color,
                                          Optional ByVal BackgroundIcon As Icon = Nothing,
                                          Optional ByVal IconWidth As Integer = 16, Optional ByVal IconHeight As Integer = 16) As Icon

        ' Both the brush and the bitmap are disposed before returning; the caller owns only the
        ' returned Icon.
        Dim objBrush As Brush = New SolidBrush(Colour)
        Dim objBitmap As Bitmap

        ' A new Bitmap starts fully transparent, so areas with no background or text stay clear.
        objBitmap = New Bitmap(IconWidth, IconHeight)
        Dim objCanvas As Graphics

        objCanvas = Graphics.FromImage(objBitmap)


        'If we are adding text to a pre-existing background, draw the background first.
        If (Not IsNothing(BackgroundIcon)) Then
            objCanvas.InterpolationMode = InterpolationMode.HighQualityBicubic
            Using objBackground As Bitmap = BackgroundIcon.ToBitmap()
                objCanvas.DrawImage(objBackground, 0, 0, IconWidth, IconHeight)
            End Using
        Else
            'Start with a transparant backgound.
            objCanvas.Dispose()
            objCanvas = Graphics.FromImage(objBitmap)
        End If

        'Draw  the text.
        objCanvas.DrawString(Text, Font, objBrush, 0, 0)

        'Get the HIcon handle
        Dim hIcon As IntPtr = objBitmap.GetHicon()

        'Copy the icon around the window-native HIcon handle; the copy owns its own handle, so the
        'HIcon is destroyed (Windows only, as Mono elsewhere has no user32).
        Dim objIcon As Icon = CType(Icon.FromHandle(hIcon).Clone(), Icon)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcon)

        'Release the canvas, the Bitmap and the Brush.
        objCanvas.Dispose()
        objBitmap.Dispose()
        objBrush.Dispose()
        objBitmap = Nothing
        objBrush = Nothing

        'Return the icon wrapper.
        Return objIcon
    End Function

    Public Shared Sub addToLog(ByVal strText As String, ByVal strFileName As String, Optional ByVal strHeader As String = "")
        Dim intFileHandle As Short
        Dim bolFirstLinePrint As Boolean = False
        ' Any I/O error is skipped silently, so a failed write loses the line and the caller is
        ' not told.
        On Error Resume Next
        ' The header is written only when one is given and the file did not exist before it was
        ' opened. OpenMode.Append then creates the file, so the header ends up first.
        If strHeader <> "" Then
            If File.Exists(strFileName) = False Then
                bolFirstLinePrint = True
            End If
        End If

        intFileHandle = FreeFile()
        FileOpen(intFileHandle, strFileName, OpenMode.Append)
        If bolFirstLinePrint = True Then
            PrintLine(intFileHandle, strHeader)
        End If
        ' Each entry is the current local date and time, a tab, and then the text.
        PrintLine(intFileHandle, Now & vbTab & strText)
        FileClose(intFileHandle)
    End Sub
    Public Shared Function ConvertBytes(ByVal theBytes As String) As String
        Try
            ' theBytes is a string compared with numbers, so it is converted to Double.
            ' Non-numeric input throws, and the Catch then returns the input unchanged.
            If theBytes > 1073741824 Then
                ' The tests use strictly greater than, so exactly 1024 stays "1024 bytes".
                ' "1572864" is over 1048576 and gives 1.5, shown as "1.5 MB".
                ConvertBytes = CStr(Math.Round((theBytes / 1073741824), 2)) & " GB"
            ElseIf theBytes > 1048576 Then
                ConvertBytes = CStr(Math.Round((theBytes / 1048576), 2)) & " MB"
            ElseIf theBytes > 1024 Then
                ConvertBytes = CStr(Math.Round((theBytes / 1024), 2)) & " KB"
            Else
                ConvertBytes = theBytes & " bytes"
            End If
        Catch ex As Exception
            ConvertBytes = theBytes
        End Try
    End Function

    'check for a null value, return a non-null value if found
    Public Shared Function nZ(ByVal valueToCheck As Object, Optional ByVal valueToReturnIfNull As Object = 0) As Object
        On Error Resume Next
        ' Only DBNull is replaced; Nothing and all other values are returned as they are. The
        ' default replacement is 0.
        If IsDBNull(valueToCheck) Then
            nZ = valueToReturnIfNull
        Else
            nZ = valueToCheck
        End If
    End Function
    'provide a good path naming convention: the path ends with IO.Path.DirectorySeparatorChar
    Public Shared Function ProperPath(ByVal thePath As String) As String
        On Error Resume Next
        ' Mid from the last position yields the final character, so the separator is appended only
        ' when it is not already there.
        If Mid(thePath, Len(thePath)) = IO.Path.DirectorySeparatorChar Then
            ProperPath = thePath
        Else
            ProperPath = thePath & IO.Path.DirectorySeparatorChar
        End If
    End Function

    Public Shared Sub progSettingsUpgrade()
        On Error Resume Next
        ' Copies settings from an earlier version once, then clears the flag so later calls skip
        ' the upgrade. The cleared flag is not saved here.
        If My.Settings.CallUpgrade = True Then
            My.Settings.Upgrade()
            My.Settings.CallUpgrade = False

        End If

    End Sub
End Class
