/*
 * Container registrations for the shared services. MessageBus is scoped, with one instance per
 * container scope, and each instance joins MessageBus's static set, so PublishWide reaches the
 * buses of every live scope. Windsor disposes scoped components when their scope ends, which
 * removes each bus from that set. TaskRunnerFactory is a singleton, and both methods return the
 * container for chaining.
 */
using Castle.MicroKernel.Registration;
using Castle.Windsor;
using OfficeIntegration.Common.Messaging;
using OfficeIntegration.Common.TaskRunner;

namespace OfficeIntegration.Common
{
    public static class WindsorContainerExtensions
    {
        public static IWindsorContainer AddMessageBus( this IWindsorContainer container )
        {
            container.Register( Component.For<MessageBus>().LifestyleScoped() );
            return container;
        }

        public static IWindsorContainer AddTaskRunnerFactory( this IWindsorContainer container )
        {
            container.Register( Component.For<TaskRunnerFactory>().LifestyleSingleton() );
            return container;
        }
    }
}
