' The billing group a lesson's fees belong to.
Public Enum BILLING_GROUP_NAME
    UNKNOW = 0
    CONTRACT_TUTION_FEE = 1
    START_TUTION_FEE = 2
End Enum
