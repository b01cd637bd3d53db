' Module-wide state plus one fixed column index for each analysed component; the indices run 5
' through 30 in a fixed order, followed by the total.
Partial Module CIPW
    Public FR As Single
    Public CalcFr As Integer
    Private mValue1 As Long, mValue2 As Long, mFlag As Boolean
    ''' <summary>
    ''' In VB.NET an unTyped name takes the next As clause, so RangeOfData is Integer and q is
    ''' Single.
    ''' </summary>
    Private RangeOfData, Num1 As Integer, q, NumRecords As Single

#Region "CIPW Norm Code"

    ''' <summary>
    ''' Indices are consecutive, so inserting a column means renumbering every constant after it.
    ''' </summary>
    Public Const SiCol = 5
    Public Const TiCol = 6
    Public Const AlCol = 7
    Public Const Fe2O3Col = 8
    Public Const FeOCol = 9
    Public Const MnCol = 10
    Public Const MgCol = 11
    Public Const CaCol = 12
    Public Const NaCol = 13
    Public Const KCol = 14
    Public Const PCol = 15
    Public Const H2O1Col = 16
    Public Const H2O2Col = 17
    Public Const CO2Col = 18
    Public Const OtherCol = 19
    Public Const ZRCol = 20
    Public Const CR2O3Col = 21
    Public Const V2O3Col = 22
    Public Const NiOCol = 23
    Public Const CoOCol = 24
    Public Const BaOCol = 25
    Public Const SrOCol = 26
    Public Const Rb2OCol = 27
    Public Const FCol = 28
    Public Const CLCol = 29
    Public Const SCol = 30
    ''' <summary>
    ''' Placed one past the last component column.
    ''' </summary>
    Public Const TotalCol = 31

#End Region

End Module
