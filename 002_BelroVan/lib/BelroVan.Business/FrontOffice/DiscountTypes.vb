''' <summary>
''' The kind of a discount code (DiscountCode.DiscountType): 1 a percentage off the rate, 2 an
''' amount off, 0 fixed (override, seasonal) rates per number of people (the discount set-up's
''' Excp/Fixed), 4 a stay-period discount (a percentage, no rates), 5 a gift certificate (an amount,
''' no rates). The rate screens name the kinds differently; the names of one kind share its value.
''' </summary>
Public Enum enDiscountType As Integer
    Percentage = 1
    Percent = 1
    Amount = 2
    FlatAmount = 2
    Dollar = 2
    Fixed_Rate = 0
    Rate = 0
    Seasonal = 0
    Stay_Period = 4
    Gift_Certificate = 5
End Enum

''' <summary>
''' The commands the allocation screen queues for the TwoWay central reservation system when a
''' season's rows are removed, by the proxy command they are sent as (the form's eCmdType): a
''' room type's (market's) row as an overall update, a plan code's row as a specific update, and
''' the plan code's guarantee.
''' </summary>
Public Enum TWActivity As Integer
    OP_MARKET_DELETE = 2
    OP_PLANCODE_DELETE = 3
    OP_GUARANTEE = 4
End Enum
