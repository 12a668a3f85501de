' Lists the input item kinds a user report can show, from plain and number-only text boxes through
' date, time and document ranges to goods, partner, user and object lookups, numbered 0 to 26.
Namespace UsersReports
Public Enum TItemType
    TextBox = 0
    ComboBox = 1
    OnlyNumberTextBox = 2
    ComboOnlyNumberTextBox = 3
    DocumentNumberRestrict = 4
    DateRestrict = 5
    GoodsCode = 6
    GoodsName = 7
    GoodsGroup = 8
    PartnerCode = 9
    PartnerCompany = 10
    PartnerMOL = 11
    PartnerGroup = 12
    UserCode = 13
    UserName = 14
    UserGroup = 15
    ObjectsCode = 16
    ObjectsName = 17
    ObjectsGroup = 18
    ObjectsCombo = 19
    OneDate = 20
    DateTimeRestrict = 21
    PaymentType = 22
    TimeRestrict = 23
    YearsCombo = 24
    VATGroupsCombo = 25
    MultiGoodsGroups = 26
End Enum
End Namespace
