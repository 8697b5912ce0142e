' Shared helpers that check and reshape user-typed times using the current culture's separator and
' AM/PM designators. The class also reads the device owner name from the registry. Program and
' RegistrationForm check registration codes against that name.
Imports System
Public Class Utility

    ''' <summary>
    ''' The quoted literals fix '-', 'T' and ':' regardless of culture, so values always read as
    ''' yyyy-MM-ddTHH:mm:ss.
    ''' </summary>
    Public Const SORTABLE_DATETIME_FORMAT As String = "yyyy'-'MM'-'dd'T'HH':'mm':'ss"

    Public Sub New()



    End Sub

    Public Shared Function ValidateTimeString(ByVal text As String) As Boolean

        ' Accepts 12-hour times with a required AM/PM suffix, such as "9:05 pm" or "09.05PM", or
        ' 24-hour times such as "23:59". The separator may be ':', '.' or the culture's
        ' TimeSeparator, inserted after a backslash in the pattern.
        Dim timeRegex As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(String.Format("^((([0]?[1-9]|1[0-2])(:|\.|\{0})[0-5][0-9]( )?(AM|am|aM|Am|a.m.|PM|pm|pM|Pm|p.m.))|(([0]?[0-9]|1[0-9]|2[0-3])(:|\.|\{0})[0-5][0-9]))$", System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator))
        Return timeRegex.IsMatch(text)

    End Function
    Public Shared Function ParseTimeString(ByVal timestring As String) As String

        timestring = timestring.ToUpper()

        ' Only text with no separator is reshaped; "9:05 PM" comes back uppercased but otherwise
        ' unchanged.
        If timestring.IndexOf(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator) = -1 Then

            Dim designator As String = String.Empty

            If (System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.AMDesignator.Trim().Length > 0) Then
                If timestring.IndexOf(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.AMDesignator) > -1 Then
                    ' Everything from the first designator match to the end is taken as the
                    ' designator and removed from the digits.
                    designator = timestring.Substring(timestring.IndexOf(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.AMDesignator))
                    timestring = timestring.Substring(0, timestring.Length - designator.Length).Trim()
                End If
            End If

            If designator.Length = 0 AndAlso (System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.PMDesignator.Trim().Length > 0) Then

                If timestring.IndexOf(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.PMDesignator) > -1 Then
                    designator = timestring.Substring(timestring.IndexOf(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.PMDesignator))
                    timestring = timestring.Substring(0, timestring.Length - designator.Length).Trim()
                End If

            End If

            ' Example with ':' and "PM": "905PM" gives designator "PM" and digits "905", which
            ' become "9:05" and then "9:05 PM"; "1430" becomes "14:30". Other lengths pass through
            ' unsplit.
            If timestring.Trim().Length = 3 Then
                timestring = String.Format("{0}{1}{2}", timestring.Substring(0, 1), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator, timestring.Substring(1, 2))

            ElseIf timestring.Trim().Length = 4 Then
                timestring = String.Format("{0}{1}{2}", timestring.Substring(0, 2), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator, timestring.Substring(2, 2))

            End If

            If designator.Length > 0 Then
                timestring = String.Format("{0} {1}", timestring, designator)
            End If

        End If
        Return timestring

    End Function


    Public Shared Function GetDeviceOwnerName() As String
        Dim ownerName As String = String.Empty

        Dim bytes As Byte() = Registry.GetValue(Registry.RootKey.CurrentUser, "ControlPanel\Owner", "Owner")
        If bytes IsNot Nothing Then

            ' Expects the value to hold at least 72 bytes and decodes exactly the first 72 (36
            ' UTF-16 characters) before trimming trailing nulls.
            ownerName = System.Text.Encoding.Unicode.GetString(bytes, 0, 72).TrimEnd(ChrW(0))

        End If
        ' Cuts at the first embedded null, so anything stored after the name in the buffer is
        ' dropped; an absent value gives an empty string.
        If (ownerName.IndexOf(ChrW(0)) > -1) Then
            ownerName = ownerName.Substring(0, ownerName.IndexOf(ChrW(0)))
        End If

        Return ownerName

    End Function

End Class
