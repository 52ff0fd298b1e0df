' Declares a callback signature that takes one RTData object and returns nothing.
Option Strict On
Option Explicit On
Option Compare Binary

Public Delegate Sub DataExchangeDelegate(ByVal obj As RTData)
