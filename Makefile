# make test: builds the program, the stand-ins in stubs/ and the tests, and runs the tests under Xvfb with a window manager.
# make run: builds and starts the program under Mono with the stand-ins.
APP = src/bin/Debug/net48/ScreenSaverLockSchduler.exe
XUNIT = $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
HOST = LANG=C.UTF-8 MONO_IOMAP=all LD_LIBRARY_PATH=$(CURDIR)/stubs/bin PATH=$(CURDIR)/stubs:$$PATH

.PHONY: stubs test run

stubs/bin/libuser32.so: stubs/win32.c
	mkdir -p stubs/bin
	gcc -shared -fPIC -o $@ $<
	for n in USER32 kernel32 ShFolder shell32; do ln -sf libuser32.so stubs/bin/lib$$n.so; done

stubs: stubs/bin/libuser32.so

test: stubs
	dotnet build tests
	HOME=$$(mktemp -d) $(HOST) xvfb-run -a sh -c 'openbox & sleep 2; exec mono $(XUNIT) tests/bin/Debug/net48/ScreenSaverLockSchduler.Tests.dll -noshadow -parallel none'

run: stubs
	dotnet build src
	$(HOST) mono $(APP)
