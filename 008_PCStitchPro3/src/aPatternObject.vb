' Holds an ordered list of pattern grids along with text and font settings, and caches a bounding
' rectangle of those grids in lPosition. The grid-editing methods (add, remove, replace, move,
' reposition) change the list or its grids, then call FigurePosition to rebuild the cached bounds
' and raise the modified flag. Save writes a versioned binary record through a file number: the
' header fields, then a grid count, then each grid's own Save. LoadRel9 reads that same layout
' back, while LoadRel8 reads an older, shorter layout; both end by recomputing bounds and clearing
' the modified flag.
Option Strict On
Option Explicit On

Public Class aPatternObject
  Implements IDisposable
#Region  "Variables & Constants"
  ''' <summary>
  ''' The items are untyped and are cast to aPatternGrid wherever they are read, so anything else
  ''' stored here makes those casts throw InvalidCastException. For text objects the list index is
  ''' the character's position.
  ''' </summary>
  Public theGrids As ArrayList
  Public Enum aPatObjectType
    UNKNOWN = -1
    Background
    CustomStitch
    PatObject
    PageLayout
    Text
  End Enum
  ''' <summary>
  ''' Starts as UNKNOWN from Init and is changed only by the typed constructor or by a load.
  ''' </summary>
  Public ReadOnly Property theType() As aPatObjectType
    Get
      theType = lObjectType
    End Get
  End Property
  Public Property Selected() As Boolean
    Get
      Selected = lSelected
    End Get
    Set(ByVal Value As Boolean)
      lSelected = Value
    End Set
  End Property
  ''' <summary>
  ''' Set True by the grid-editing methods and reset to False by LoadRel8, LoadRel9 and Save.
  ''' </summary>
  Public ReadOnly Property Modified() As Boolean
    Get
      Modified = lModified
    End Get
  End Property
  ''' <summary>
  ''' Returns the bounds cached by FigurePosition, which are (-1,-1,0,0) when no grid is counted.
  ''' </summary>
  Public ReadOnly Property Position() As Rectangle
    Get
      Position = lPosition
    End Get
  End Property
  ''' <summary>
  ''' Any FontType other than TrueType or StitchedFont falls through the Select and yields 0.
  ''' </summary>
  Public ReadOnly Property CharacterSize() As Integer
    Get
      Dim lSize As Integer = 0
      Select Case Me.FontType
        Case PCSText.aFontType.TrueType
          lSize = TTCharSize
        Case PCSText.aFontType.StitchedFont
          lSize = StitchedFontHeight
      End Select
      CharacterSize = lSize
    End Get
  End Property
  Public ID As String
  Public Title As String
  Public TTFontName As String
  Public TTCharSize As Integer
  Public TTBold As Boolean
  Public TTItalic As Boolean
  Public TTStrikeOut As Boolean
  Public TTUnderline As Boolean
  Public FixedWidth As Integer
  Public Alignment As PCSText.aFontAlingment
  Public StitchedFont As String
  Public StitchedFontHeight As Integer
  Public FontType As PCSText.aFontType
  Public TextPosition As Point

  Private lPosition As Rectangle
  ''' <summary>
  ''' Written first by Save. LoadRel9 compares the stored value against 1 to decide whether
  ''' TextPosition is present in the record.
  ''' </summary>
  Private Const FileVersion As Integer = 2
  Private lObjectType As aPatObjectType
  Private lSelected As Boolean
  Private lModified As Boolean
  Private Disposed As Boolean = False
#End Region
#Region  "Instancing and Destructors"
  Public Sub New()
    PCStitchDEBUG.DebugInfo("New Instance:", "aPatternObject")
    Init()
  End Sub
  ''' <summary>
  ''' The type must be assigned after Init, because Init resets it to UNKNOWN.
  ''' </summary>
  Public Sub New(ByVal lType As aPatObjectType)
    PCStitchDEBUG.DebugInfo("New Instance:", "aPatternObject")

    Init()
    lObjectType = lType
  End Sub
  ''' <summary>
  ''' FixedWidth is -1 by default, and the position corner is (-1,-1), matching what FigurePosition
  ''' reports for an object with no counted grids.
  ''' </summary>
  Private Sub Init()
    lObjectType = aPatObjectType.UNKNOWN
    theGrids = New ArrayList
    lPosition.X = -1
    lPosition.Y = -1
    lSelected = False
    lModified = False
    TTFontName = ""
    TTCharSize = 0
    TTBold = False
    TTItalic = False
    TTStrikeOut = False
    TTUnderline = False
    FixedWidth = -1
    TextPosition.X = 0
    TextPosition.Y = 0
    StitchedFont = ""
    StitchedFontHeight = 0
    Alignment = PCSText.aFontAlingment.Left
  End Sub
  ''' <summary>
  ''' Grids are disposed whether or not disposing is True. The Disposed flag stops a second call
  ''' from disposing them again, but the debug message is logged on every call.
  ''' </summary>
  Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
    If Not Me.Disposed Then
      If disposing Then
      End If
      If Not (theGrids Is Nothing) Then
        Dim theGrid As aPatternGrid
        For Each theGrid In theGrids
          theGrid.Dispose()
        Next
      End If
    End If
    PCStitchDEBUG.DebugInfo("Disposed:", "aPatternObject")
    Disposed = True
  End Sub
  Public Overloads Sub Dispose() Implements IDisposable.Dispose
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
#End Region
#Region  "Public Functions and Subs"
  ''' <summary>
  ''' A position at or past the end appends the grid. For example, with 3 grids, position 1 inserts
  ''' before the old index 1, while position 7 becomes index 3. A negative position makes Insert
  ''' throw ArgumentOutOfRangeException.
  ''' </summary>
  Public Sub AddLetterGrid(ByVal theGrid As aPatternGrid, ByVal theCharacter As Integer, ByVal thePosition As Integer)
    '-- adds a grid to this object
    theGrid.TextCharacter = theCharacter
    If thePosition < theGrids.Count Then
      theGrids.Insert(thePosition, theGrid)
    Else
      theGrids.Add(theGrid)
    End If
    FigurePosition()
    lModified = True
  End Sub
  ''' <summary>
  ''' Builds the grid from the given geometry and cloth counts, appends it, and returns it so the
  ''' caller can fill it.
  ''' </summary>
  Public Function AddGrid(ByVal X As Integer, ByVal Y As Integer, ByVal theWidth As Integer, ByVal theHeight As Integer, ByVal ClothCountX As Integer, ByVal ClothCountY As Integer) As aPatternGrid
    '-- Adds a grid object to this object
    Dim theGrid As New aPatternGrid(X, Y, theWidth, theHeight, ClothCountX, ClothCountY)
    theGrids.Add(theGrid)
    FigurePosition()
    lModified = True
    AddGrid = theGrid
  End Function
  ''' <summary>
  ''' An index outside 0 to Count-1 is ignored without raising an error or setting the flag. The
  ''' removed grid is not disposed here.
  ''' </summary>
  Public Sub RemoveGrid(ByVal theIndex As Integer)
    '-- attempts to remove a grid from this object
    Dim U As Integer = theGrids.Count
    Dim s As Integer = theGrids.Count
    If theIndex >= 0 And theIndex < theGrids.Count Then
      theGrids(theIndex) = Nothing
      theGrids.RemoveAt(theIndex)
      lModified = True
      FigurePosition()
    End If
  End Sub
  ''' <summary>
  ''' There is no bounds check, so an invalid Index throws from the ArrayList indexer. The replaced
  ''' grid is not disposed.
  ''' </summary>
  Public Sub ReplaceGrid(ByVal theGrid As aPatternGrid, ByVal Index As Integer)
    '-- Replaces a Grid with another grid
    theGrids(Index) = theGrid
    FigurePosition()
    lModified = True
  End Sub


  ''' <summary>
  ''' Tests against the cached bounds. Rectangle.Contains includes the left and top edges but
  ''' excludes the right and bottom edges.
  ''' </summary>
  Public Function Contains(ByVal gp As aGridPoint) As Boolean
    Contains = Me.Position.Contains(gp.X, gp.Y)
  End Function
  ''' <summary>
  ''' Every grid is shifted by the offset from the current bounds corner to (x,y), so the grids keep
  ''' their layout relative to one another. For example, with bounds at (2,1) and a target of (5,4),
  ''' each grid moves by (3,3). Unlike Move, this leaves TextPosition unchanged.
  ''' </summary>
  Public Sub SetPosition(ByVal x As Integer, ByVal y As Integer)
    '-- sets the position of this object
    Dim lMoveX As Integer = x - lPosition.X
    Dim lMoveY As Integer = y - lPosition.Y
    Dim i As Integer
    Dim theGrid As aPatternGrid
    For i = 0 To theGrids.Count - 1
      theGrid = CType(theGrids(i), aPatternGrid)
      theGrid.Move(lMoveX, lMoveY)
    Next
    lModified = True
    FigurePosition()
  End Sub
  ''' <summary>
  ''' Shifts TextPosition by the same amount as the grids, so text placement stays aligned with
  ''' them.
  ''' </summary>
  Public Sub Move(ByVal xMove As Integer, ByVal yMove As Integer)
    '-- moves this object
    Dim i As Integer
    Dim theGrid As aPatternGrid
    For i = 0 To theGrids.Count - 1
      theGrid = CType(theGrids(i), aPatternGrid)
      theGrid.Move(xMove, yMove)
    Next
    lModified = True
    TextPosition.X += xMove
    TextPosition.Y += yMove
    FigurePosition()
  End Sub
  ''' <summary>
  ''' The index is not checked, so an out-of-range value throws from the ArrayList.
  ''' </summary>
  Public Sub MoveGrid(ByVal lGridIndex As Integer, ByVal xMove As Integer, ByVal yMove As Integer)
    '-- moves a particular grid
    Dim theGrid As aPatternGrid
    theGrid = CType(theGrids.Item(lGridIndex), aPatternGrid)
    theGrid.Move(xMove, yMove)
    FigurePosition()
    lModified = True
  End Sub
  ''' <summary>
  ''' Places a single grid at an absolute position and then rebuilds the object's bounds around it.
  ''' </summary>
  Public Sub SetGridPosition(ByVal lGridIndex As Integer, ByVal xPOS As Integer, ByVal yPOS As Integer)
    Dim theGrid As aPatternGrid
    theGrid = CType(theGrids.Item(lGridIndex), aPatternGrid)
    theGrid.SetPosition(xPOS, yPOS)
    FigurePosition()
    lModified = True
  End Sub
  ''' <summary>
  ''' Copies only identity and text settings. Grids, object type, selection, modified flag and
  ''' cached bounds are left as they are on the target.
  ''' </summary>
  Public Sub CopyPropertiesTo(ByVal TargetObject As aPatternObject)
    '-- copies properties from one object to another object
    TargetObject.ID = ID
    TargetObject.Title = Title
    TargetObject.FontType = FontType
    TargetObject.Alignment = Alignment
    TargetObject.TTFontName = TTFontName
    TargetObject.TTCharSize = TTCharSize
    TargetObject.TTBold = TTBold
    TargetObject.TTItalic = TTItalic
    TargetObject.TTStrikeOut = TTStrikeOut
    TargetObject.TTUnderline = TTUnderline
    TargetObject.StitchedFont = StitchedFont
    TargetObject.StitchedFontHeight = StitchedFontHeight
    TargetObject.FixedWidth = FixedWidth
    TargetObject.TextPosition.X = TextPosition.X
    TargetObject.TextPosition.Y = TextPosition.Y
  End Sub
  ''' <summary>
  ''' Disposes every grid and starts an empty list. It neither recomputes the bounds nor sets the
  ''' modified flag, so Position keeps its last value until the next FigurePosition call.
  ''' </summary>
  Public Sub Clear()
    Dim theGrid As aPatternGrid
    If Not (theGrids Is Nothing) Then
      For Each theGrid In theGrids
        theGrid.Dispose()
        theGrid = Nothing
      Next
      theGrids = Nothing
    End If
    theGrids = New ArrayList
  End Sub
  Public Function GetCharacterCount() As Integer
    '-- returns the number of characters in this object (Text only)
    GetCharacterCount = theGrids.Count
  End Function
  ''' <summary>
  ''' Returns -1 for an index past the end. A negative index is not checked and throws from the
  ''' ArrayList.
  ''' </summary>
  Public Function GetCharacter(ByVal Index As Integer) As Integer
    '-- returns the character index at the specified index (aFontLibrary coding)
    GetCharacter = -1
    If (Index) < theGrids.Count Then
      GetCharacter = CType(theGrids.Item(Index), aPatternGrid).TextCharacter
    End If
  End Function
  ''' <summary>
  ''' Returns (-1,-1,0,0) when GetCharacterGrid finds no grid. Otherwise the corner comes from the
  ''' grid's Position and the size from its Width and Height.
  ''' </summary>
  Public Function GetCharacterPosition(ByVal Index As Integer) As Rectangle
    '-- returns the position of the character grid for the specified index
    Dim lReturn As Rectangle
    Dim theGrid As aPatternGrid = Nothing
    lReturn.X = -1
    lReturn.Y = -1
    lReturn.Width = 0
    lReturn.Height = 0
    theGrid = GetCharacterGrid(Index)
    If Not (theGrid Is Nothing) Then
      lReturn.X = theGrid.Position.X
      lReturn.Y = theGrid.Position.Y
      lReturn.Width = theGrid.Width
      lReturn.Height = theGrid.Height
    End If
    GetCharacterPosition = lReturn
  End Function
  Public Function GetCharacterGrid(ByVal Index As Integer) As aPatternGrid
    '-- returns the character grid for the specified index
    Dim lReturn As aPatternGrid = Nothing
    If (Index) >= 0 And (Index) < theGrids.Count Then
      lReturn = CType(theGrids.Item(Index), aPatternGrid)
    End If
    GetCharacterGrid = lReturn
  End Function
  ''' <summary>
  ''' The colour is taken from the first grid only, through GetFirstPaletteIndex.
  ''' </summary>
  Public Function GetCharacterColorIndex() As Integer
    '-- returns the color index of the character grid (return -1)=no grids
    Dim lIndex As Integer = -1
    Dim theGrid As aPatternGrid = Nothing
    theGrid = GetCharacterGrid(0)
    If theGrid Is Nothing = False Then
      lIndex = theGrid.GetFirstPaletteIndex()
    End If
    GetCharacterColorIndex = lIndex
  End Function
  ''' <summary>
  ''' Fields must be read in exactly the order Save writes them, starting with the version number.
  ''' Loaded grids are appended to whatever theGrids already holds. The stored bounds are
  ''' overwritten by FigurePosition at the end.
  ''' </summary>
  Public Sub LoadRel9(ByVal intFnum As Integer)
    Dim i, lInt, lVersion As Integer
    FileGet(intFnum, lVersion)
    FileGet(intFnum, lInt)
    lObjectType = CType(lInt, aPatObjectType)
    ID = DiskFuncs.ReadStringBytes(intFnum)
    Title = DiskFuncs.ReadStringBytes(intFnum)
    FileGet(intFnum, lInt) 'Integer 
    lPosition.X = lInt
    FileGet(intFnum, lInt) 'Integer 
    lPosition.Y = lInt
    FileGet(intFnum, lInt) 'Integer 
    lPosition.Width = lInt
    FileGet(intFnum, lInt) 'Integer 
    lPosition.Height = lInt
    TTFontName = DiskFuncs.ReadStringBytes(intFnum)
    FileGet(intFnum, lInt) 'Integer 
    TTCharSize = lInt
    FileGet(intFnum, TTBold) 'boolaen 
    FileGet(intFnum, TTItalic) 'boolaen 
    FileGet(intFnum, TTStrikeOut) 'boolaen 
    FileGet(intFnum, TTUnderline) 'boolaen 
    FileGet(intFnum, lInt) 'Integer 
    Alignment = CType(lInt, PCSText.aFontAlingment)
    StitchedFont = DiskFuncs.ReadStringBytes(intFnum)
    FileGet(intFnum, lInt) 'Integer 
    StitchedFontHeight = lInt
    FileGet(intFnum, lInt) 'Integer 
    FontType = CType(lInt, PCSText.aFontType)
    FileGet(intFnum, FixedWidth) 'Integer 
    ' Version 1 records have no TextPosition, so the current value is kept, which is (0,0) on a
    ' freshly constructed object.
    If lVersion > 1 Then
      FileGet(intFnum, lInt) 'Integer 
      TextPosition.X = lInt
      FileGet(intFnum, lInt) 'Integer 
      TextPosition.Y = lInt
    End If
    ' The grid count follows the header. A count of zero or less loads no grids.
    FileGet(intFnum, lInt) 'Integer 
    For i = 0 To lInt - 1
      ' Each grid is constructed and then filled by its own LoadRel9 in stream order, so grid
      ' records must follow one another with no gap.
      Dim theGrid As New aPatternGrid(0, 0, 1, 1, 1, 1)
      theGrid.LoadRel9(intFnum)
      theGrids.Add(theGrid)
    Next
    FigurePosition()
    lModified = False
  End Sub
  ''' <summary>
  ''' The older layout has no version number and no font or text fields, so those keep their current
  ''' values. Only the type, ID, title, bounds and grids are read.
  ''' </summary>
  Public Sub LoadRel8(ByVal intFnum As Integer)
    Dim i, lInt As Integer
    FileGet(intFnum, lInt) 'Integer 
    lObjectType = CType(lInt, aPatObjectType)
    ID = DiskFuncs.ReadStringBytes(intFnum)
    Title = DiskFuncs.ReadStringBytes(intFnum)
    FileGet(intFnum, lInt) 'Integer 
    lPosition.X = lInt
    FileGet(intFnum, lInt) 'Integer 
    lPosition.Y = lInt
    FileGet(intFnum, lInt) 'Integer 
    lPosition.Width = lInt
    FileGet(intFnum, lInt) 'Integer 
    lPosition.Height = lInt
    FileGet(intFnum, lInt) 'Integer 
    For i = 0 To lInt - 1
      Dim theGrid As New aPatternGrid(0, 0, 1, 1, 1, 1)
      theGrid.LoadRel8(intFnum)
      theGrids.Add(theGrid)
    Next
    FigurePosition()
    lModified = False
  End Sub
  ''' <summary>
  ''' The cached bounds are written so the layout matches what LoadRel9 expects, even though loading
  ''' recomputes them.
  ''' </summary>
  Public Sub Save(ByVal intFnum As Integer)
    Dim i, lInt As Integer
    '-- Save version
    FilePut(intFnum, FileVersion)
    FilePut(intFnum, CInt(lObjectType))
    Call DiskFuncs.WriteStringBytes(intFnum, ID)
    Call DiskFuncs.WriteStringBytes(intFnum, Title)
    FilePut(intFnum, Position.X)
    FilePut(intFnum, Position.Y)
    FilePut(intFnum, Position.Width)
    FilePut(intFnum, Position.Height)
    Call DiskFuncs.WriteStringBytes(intFnum, TTFontName)
    FilePut(intFnum, TTCharSize)
    FilePut(intFnum, TTBold)
    FilePut(intFnum, TTItalic)
    FilePut(intFnum, TTStrikeOut)
    FilePut(intFnum, TTUnderline)
    FilePut(intFnum, CInt(Alignment))
    Call DiskFuncs.WriteStringBytes(intFnum, StitchedFont)
    FilePut(intFnum, StitchedFontHeight)
    FilePut(intFnum, CInt(FontType))
    FilePut(intFnum, FixedWidth)
    FilePut(intFnum, TextPosition.X)
    FilePut(intFnum, TextPosition.Y)
    '-- save the grids
    lInt = theGrids.Count
    FilePut(intFnum, lInt)
    For i = 0 To theGrids.Count - 1
      Dim theGrid As aPatternGrid
      theGrid = CType(theGrids.Item(i), aPatternGrid)
      theGrid.Save(intFnum)
    Next
    lModified = False
  End Sub
#End Region
#Region  "Private Functions and Subs"
  ''' <summary>
  ''' Rebuilds the cached bounds as the union of the grid rectangles. It resets first, so an object
  ''' with no counted grids reports (-1,-1,0,0).
  ''' </summary>
  Private Sub FigurePosition()
    '-- Figures outs the current position of this object
    lPosition.X = -1
    lPosition.Y = -1
    lPosition.Width = 0
    lPosition.Height = 0
    Dim i As Integer
    Dim theGrid As aPatternGrid
    Dim GridRect As Rectangle
    Dim lFirst As Boolean = True
    For i = 0 To theGrids.Count - 1
      theGrid = CType(theGrids(i), aPatternGrid)
      GridRect = theGrid.Position
      ' A grid whose right edge X+Width is 0 or less is left out of the bounds, for example a grid
      ' at X=-5 with Width 5. The test uses Width, while the rectangle that is unioned comes from
      ' the grid's Position.
      If theGrid.Position.X + theGrid.Width > 0 Then
        ' Grids reporting IsZeroWidthWithLines count as one column wide, whatever their stored width.
        If theGrid.IsZeroWidthWithLines() Then GridRect.Width = 1
        ' The first counted grid seeds the rectangle instead of being unioned
        ' with an empty one. For example, grids (2,3,4,5) and (10,1,2,2) give (2,1,10,7).
        If lFirst Then
          lPosition.X = GridRect.X
          lPosition.Y = GridRect.Y
          lPosition.Width = GridRect.Width
          lPosition.Height = GridRect.Height
          lFirst = False
        Else
          lPosition = Rectangle.Union(lPosition, GridRect)
        End If
      End If
    Next
  End Sub
#End Region
End Class
