Public Class clsTIHInfo

    Public Circumstance As String

    Public SmallIsolateI As String
    Public SmallIsolateM As String

    Public SmallDayProtectI As String
    Public SmallDayProtectM As String

    Public SmallNightProtectI As String
    Public SmallNightProtectM As String

    Public LargeIsolateI As String
    Public LargeIsolateM As String

    Public LargeDayProtectI As String
    Public LargeDayProtectM As String

    Public LargeNightProtectI As String
    Public LargeNightProtectM As String

    Public Sub New()

        'instantiate all variables
        Circumstance = ""
        ' Every field starts as an empty string, so a reader never meets Nothing in a field that
        ' was not filled.
        SmallIsolateI = ""
        SmallIsolateM = ""
        SmallDayProtectI = ""
        SmallDayProtectM = ""
        SmallNightProtectI = ""
        SmallNightProtectM = ""
        LargeIsolateI = ""
        LargeIsolateM = ""
        LargeDayProtectI = ""
        LargeDayProtectM = ""
        LargeNightProtectI = ""
        LargeNightProtectM = ""

    End Sub

End Class
