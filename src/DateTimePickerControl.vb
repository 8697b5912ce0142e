Namespace DateTimePickerControl

    ''' <summary>
    ''' The date picker that EditProfile places over its pnlQuitDate panel. The framework's own
    ''' picker does the work.
    ''' </summary>
    Public Class DateTimePicker
        Inherits System.Windows.Forms.DateTimePicker
    End Class

    ''' <summary>
    ''' Takes the framework's values, so a format set here is the one the picker shows.
    ''' </summary>
    Public Enum DateTimePickerFormat
        [Short] = System.Windows.Forms.DateTimePickerFormat.Short
    End Enum

End Namespace
