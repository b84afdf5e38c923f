' Initial_CurvePoint fills three module-level two-dimensional string tables with fixed lists of
' numbers. Until it runs, the arrays are Nothing, so callers must run it before reading them. Each
' entry is a 40-character string of eight numbers, each right-aligned in a five-character field.
' The first index (0 or 1) picks one of two strings that share the same second index. Every call
' rebuilds all three tables with ReDim, so any values stored in them since the last call are
' replaced by these defaults.
Imports SmartGen.Common
Module Mod_SersorPoint
    ''' <summary>
    ''' Declared without bounds. Initial_CurvePoint gives this table and the temperature table the
    ''' shape (1, 9), so valid indices run 0 to 1 by 0 to 9.
    ''' </summary>
    Public Edit_OilIn_Curve(,) As String
    Public Edit_TemIn_Curve(,) As String
    ''' <summary>
    ''' Gets the smaller shape (1, 5), so second indices 6 to 9, valid in the other two tables,
    ''' throw IndexOutOfRangeException here.
    ''' </summary>
    Public Edit_FuelIn_Curve(,) As String
    Public Sub Initial_CurvePoint()
        ReDim Edit_TemIn_Curve(1, 9)
        ' Slots 0, 1, 8 and 9 hold identical strings in both rows of this table.
        Edit_TemIn_Curve(0, 0) = "    0   21   28   39   56  116  258  300"
        Edit_TemIn_Curve(0, 1) = "    0   21   28   39   56  116  258  300"
        Edit_TemIn_Curve(0, 2) = "    0   32   64   96  128  192  256  480"
        Edit_TemIn_Curve(0, 3) = "   19   32   56   77  106  217  327  508"
        Edit_TemIn_Curve(0, 4) = "    0   17   28   36   64  128  288  732"
        Edit_TemIn_Curve(0, 5) = "    0   47   77  133  246  480  480  480"
        Edit_TemIn_Curve(0, 6) = "   55   76  106  197  426  952  952  952"
        Edit_TemIn_Curve(0, 7) = "   13   18   23   32   41   61  102  220"
        Edit_TemIn_Curve(0, 8) = "    0   21   28   39   56  116  258  300"

        Edit_TemIn_Curve(0, 9) = "    0   21   28   39   56  116  258  300"

        Edit_TemIn_Curve(1, 0) = "  140  110  100   90   80   60   40   20"
        Edit_TemIn_Curve(1, 1) = "  140  110  100   90   80   60   40   20"
        Edit_TemIn_Curve(1, 2) = "  163  110   85   73   64   53   44   35"
        Edit_TemIn_Curve(1, 3) = "  140  120  100   90   80   60   50   40"
        Edit_TemIn_Curve(1, 4) = "  180  130  110  100   80   60   40   20"
        Edit_TemIn_Curve(1, 5) = "  140  120  100   80   60   35   35   35"
        Edit_TemIn_Curve(1, 6) = "  140  120  100   80   60   40   40   40"
        Edit_TemIn_Curve(1, 7) = "  120  110  100   90   80   70   60   40"
        Edit_TemIn_Curve(1, 8) = "  140  110  100   90   80   60   40   20"
        Edit_TemIn_Curve(1, 9) = "  140  110  100   90   80   60   40   20"

        ' ReDim without Preserve discards whatever the oil table held before.
        ReDim Edit_OilIn_Curve(1, 9)
        Edit_OilIn_Curve(0, 0) = "   25   35   59   98  134  162  192  200"
        Edit_OilIn_Curve(0, 1) = "   25   35   59   98  134  162  192  200"
        Edit_OilIn_Curve(0, 2) = "    0   16   32   48   64   96  128  176"
        Edit_OilIn_Curve(0, 3) = "   25   35   59   98  134  162  192  200"
        Edit_OilIn_Curve(0, 4) = "   15   24   48   88  119  149  177  200"
        Edit_OilIn_Curve(0, 5) = "    0   10   49   88  119  149  178  240"
        Edit_OilIn_Curve(0, 6) = "    0   38   62  101  127  160  206  207"
        Edit_OilIn_Curve(0, 7) = "   12   58   93  124  152  184  250  251"
        Edit_OilIn_Curve(0, 8) = "   15   30   50   86  100  132  168  200"
        Edit_OilIn_Curve(0, 9) = "   15   30   50   86  100  132  168  200"

        Edit_OilIn_Curve(1, 0) = "    0    0  200  400  600  800 1000 1000"
        Edit_OilIn_Curve(1, 1) = "    0    0  200  400  600  800 1000 1000"
        Edit_OilIn_Curve(1, 2) = "    0    0  179  241  338  503  703 1034"
        Edit_OilIn_Curve(1, 3) = "    0    0  200  400  600  800 1000 1000"
        Edit_OilIn_Curve(1, 4) = "    0    0  200  400  600  800 1000 1000"
        Edit_OilIn_Curve(1, 5) = "    0    0  200  400  600  800 1000 1000"
        ' Unlike every other string in this table, this one falls from 1034 to 0 instead of
        ' rising.
        Edit_OilIn_Curve(1, 6) = " 1034 1034  758  483  345  207   69    0"
        Edit_OilIn_Curve(1, 7) = "    0  200  400  600  800 1000 1000 1000"
        Edit_OilIn_Curve(1, 8) = "    0  100  200  400  500  700 1000 1000"
        Edit_OilIn_Curve(1, 9) = "    0  100  200  400  500  700 1000 1000"

        ' Only six slots are allocated here, and all six hold the same pair of strings.
        ReDim Edit_FuelIn_Curve(1, 5)
        Edit_FuelIn_Curve(0, 0) = "    0   20   40   80  100  120  160  200"
        Edit_FuelIn_Curve(0, 1) = "    0   20   40   80  100  120  160  200"
        Edit_FuelIn_Curve(0, 2) = "    0   20   40   80  100  120  160  200"
        Edit_FuelIn_Curve(0, 3) = "    0   20   40   80  100  120  160  200"
        Edit_FuelIn_Curve(0, 4) = "    0   20   40   80  100  120  160  200"
        Edit_FuelIn_Curve(0, 5) = "    0   20   40   80  100  120  160  200"

        ' Each row-1 fuel value is exactly half the row-0 value in the same field, e.g. 160 in row
        ' 0 against 80 in row 1.
        Edit_FuelIn_Curve(1, 0) = "    0   10   20   40   50   60   80  100"
        Edit_FuelIn_Curve(1, 1) = "    0   10   20   40   50   60   80  100"
        Edit_FuelIn_Curve(1, 2) = "    0   10   20   40   50   60   80  100"
        Edit_FuelIn_Curve(1, 3) = "    0   10   20   40   50   60   80  100"
        Edit_FuelIn_Curve(1, 4) = "    0   10   20   40   50   60   80  100"
        Edit_FuelIn_Curve(1, 5) = "    0   10   20   40   50   60   80  100"
    End Sub


End Module
