/*
 * Connectors implement one call: send a recharge, return the provider's reply.
 */
using GateWayLogic.DTO;

namespace GateWayLogic.Logic
{
    /// <summary>A recharge provider's connector.</summary>
    public interface IdoRecharge
    {
        RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg);
    }
}
