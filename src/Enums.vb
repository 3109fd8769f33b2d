#Region " Enumerators "
''' <summary>
''' Freq - Holds the value to indicate how often a transaction will occur.
''' </summary>
''' <remarks>The first value is 1.</remarks>
<System.Serializable()> Public Enum Freq As Byte
    ''' <summary>
    ''' Starting at 1 leaves 0 outside the enum, so an unset Freq field holds no named value. Later
    ''' members count on from here (Daily = 2, Yearly = 9), so inserting or reordering members
    ''' changes the numbers already stored.
    ''' </summary>
    OneOff = 1
    Daily
    Weekly
    Fortnightly
    FourWeekly
    Monthly
    Quarterly
    HalfYearly
    Yearly
End Enum

''' <summary>
''' eDateRangeType - Used with dates in FilterDate objects, and DateRangeControls
''' </summary>
Public Enum eDateRangeType As Byte
    ''' <summary>
    ''' Members are numbered from 0 in order. Adding one in the middle shifts every value after it.
    ''' </summary>
    Last
    From
    UpTo
    Between
    AllDates
End Enum

''' <summary>
''' eAllowDateRangeType - Used when forcing a selection from the DateRangeControl or to specify
''' which combination of options is available.
''' </summary>
Public Enum eAllowDateRangeType As Byte
    All
    LastOnly
    FromOnly
    UpToOnly
    BetweenOnly
    AllExceptLast
End Enum

''' <summary>
''' ColourScheme - specifies a colouring scheme
''' </summary>
Public Enum ColourScheme
    Blue
    Green
    Rose
    Silver
    Gold
    Ocean
    Sky
    Sunset
    Wood
End Enum

''' <summary>
''' MoneyColor - specifies the colours used by the elements of the program
''' </summary>
Public Enum MoneyColor
    Transparent
    ContainerBack
    ContainerFade
    ContainerBorder
    ContainerBase
    ContainerFore
    ContainerFlash
    ContainerFocus
    HeaderBack
    HeaderFade
    HeaderFore
    HeaderFlashBack
    HeaderFlashFade
    HeaderFlashFore
    HeaderButton
    FooterBack
    FooterFade
    FooterFore
    FooterFlashBack
    FooterFlashFade
    FooterFlashFore
    MainBackground
    Grid1
    Grid2
    GridSelectedBack
    GridSelectedFore
    Graph
End Enum
#End Region

#Region " Custom Constants (Via enum hack) "
Public Enum TransType As Byte
    ''' <summary>
    ''' All is 0, so it is the default when no filter is set.
    ''' </summary>
    All
    DepositsOnly
    WithdrawalsOnly
End Enum

Public Enum AccountStatus As Byte
    ''' <summary>
    ''' Closed is 0, so an uninitialised AccountStatus reads as Closed.
    ''' </summary>
    Closed
    Open
End Enum

''' <summary>
''' The status of a transaction, held as a Byte: 1 is cleared, 0 is not.
''' </summary>
Public Enum TransactionStatuses As Byte
    Reconciled = 1
End Enum

''' <summary>
''' The column layouts of an account's transaction list (Account.CreateTransListDataSource).
''' </summary>
Public Enum TransBrowseLayoutEnum
    ShowDepWith = 1
    ShowNet
End Enum
#End Region

#Region " ePeriodType "
Public Enum ePeriodType As Byte
    OneWeek
    TwoWeeks
    OneMonth
    TwoMonths
    ThreeMonths
    SixMonths
    OneYear
End Enum
#End Region

Public Delegate Sub ValueUpdatedEventHandler(ByVal sender As Object, ByVal e As ValueUpdatedEventArgs)
