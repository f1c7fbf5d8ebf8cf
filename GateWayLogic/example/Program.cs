using System;
using System.Linq;
using GateWayLogic.DTO;
using GateWayLogic.Logic;

// Sends one recharge through a connector chosen by name and prints what it sent and what the provider replied.
// Usage: GateWayExample <connector> <url> <user> <password> <mobile> <amount> <transid> <type> <service> [goapikey] [staff]
class Program
{
    static int Main(string[] args)
    {
        if (args.Length < 9)
        {
            Console.WriteLine("usage: GateWayExample <connector> <url> <user> <password> <mobile> <amount> <transid> <type> <service> [goapikey] [staff]");
            return 1;
        }
        Type type = typeof(IdoRecharge).Assembly.GetTypes()
            .FirstOrDefault(t => typeof(IdoRecharge).IsAssignableFrom(t) && !t.IsInterface && t.Name.Equals(args[0], StringComparison.OrdinalIgnoreCase));
        if (type == null)
        {
            Console.WriteLine("no connector named " + args[0]);
            return 1;
        }
        var connector = (IdoRecharge)Activator.CreateInstance(type);
        RechargeResponseDTO response = connector.doRecharge(new RechargeAndGatewayDTO
        {
            URL = args[1], UserName = args[2], Password = args[3], MobileNo = args[4], Amount = args[5], Transid = args[6],
            RechargeType = args[7], ServiceName = args[8], GoApiKey = args.Length > 9 ? args[9] : "", StaffName = args.Length > 10 ? args[10] : ""
        });
        Console.WriteLine("RequestUrl: " + response.RequestUrl);
        Console.WriteLine("ResponseText: " + response.ResponseText);
        return 0;
    }
}
