/*
 * Stand-in for the CAD host: the interface that the host loads an add-in through.
 */

#nullable disable
namespace SWPublished;

public interface SwAddin
{
  bool ConnectToSW(object ThisSW, int Cookie);

  bool DisconnectFromSW();
}
