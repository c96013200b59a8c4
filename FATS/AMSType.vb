' The contract kinds OCO.parse tells apart by getContractTradeType: HSI and MHI futures are
' local ("L"); MCHOF stands for the foreign futures ("F").
Public Enum AMSType As Integer
    HSIOF = ContractInformation.CONTRACT_TYPE_LOCAL_FUTURES
    MHIOF = ContractInformation.CONTRACT_TYPE_LOCAL_FUTURES
    MCHOF = ContractInformation.CONTRACT_TYPE_FOREIGN_FUTURES
End Enum
