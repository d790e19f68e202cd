/*
 * Stand-in for the CAD host: its constants, with the members that the add-in uses. The values are
 * the stand-in's own.
 */

#nullable disable
namespace SwConst;

public enum swDocumentTypes_e
{
  swDocNONE,
  swDocPART,
  swDocASSEMBLY,
  swDocDRAWING
}

public enum swWindowState_e
{
  // 0 is a view that is not minimised.
  swWindowMinimized = 1
}

public enum swEndConditions_e
{
  swEndCondBlind
}
