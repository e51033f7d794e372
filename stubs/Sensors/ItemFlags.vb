' Stands in for the hardware-monitor library's kinds of sensor readings.
Public Enum ItemFlags
    Voltage
    Clock
    Temperature
    Load
    FanSpeed
    Factor
    Current
    Level
    Capacity
    Data
    Control
    Power
End Enum
