''' <summary>
''' Holds an enum of four path kinds, numbered from Primary at 0.
''' </summary>
Module DaytonaDBPath

   Public Enum PathIndex
     Primary
     Data
     Index
     Log
   End Enum


 End Module
