''' <summary>
''' The ID scanner's library objects, shared by the reservation, booking wizard and region screens
''' that set them up and read cards through them.
''' </summary>
Module modIDScanLib
    Public clsSLib As NetScanW.SLibExClass
    Public clsImageEx As NetScanW.CImageClass
    Public clsOcr As NetScanW.COcrClass
    Public clsIdData As NetScanW.IdDataClass
    Public clsIDDataEx As NetScanWex.IdDataClass
End Module
