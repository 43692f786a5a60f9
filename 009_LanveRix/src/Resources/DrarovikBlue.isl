<?xml version="1.0" encoding="utf-8"?>
<!-- Placeholder application style library: loaded by the Infragistics AppStyling stand-in, defines no styles. -->
<styleLibrary name="DrarovikBlue" />
