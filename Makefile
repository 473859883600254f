# make test: builds the program, its stand-ins in stubs/ and the tests, and runs the tests under Xvfb.
# make run: builds and starts the program; the stand-in sensor reads $(USBMETER_FILE).
BIN = src/bin/Debug/net48
TESTBIN = tests/bin/Debug/net48
RUNNER = $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
FAKETIME = $(firstword $(wildcard /usr/lib/*/faketime/libfaketime.so.1))
export USBMETER_FILE ?= $(CURDIR)/reading.txt

# The sensor stand-in and Mono's mapping of USBMeter.dll onto it, beside a copy of Project1.exe.
define usbmeter
	gcc -Wall -shared -fPIC -o $(1)/libusbmeter.so stubs/USBMeter/usbmeter.c
	cp stubs/USBMeter/Project1.exe.config $(1)/
endef

run:
	dotnet build src/Project1.vbproj
	$(call usbmeter,$(BIN))
	mono $(BIN)/Project1.exe

# The tests move the clock by writing an offset such as +60s into $(TESTBIN)/faketime.txt.
test:
	dotnet build tests/Project1.Tests.vbproj
	$(call usbmeter,$(TESTBIN))
	echo +0s > $(TESTBIN)/faketime.txt
	xvfb-run -a env LD_PRELOAD=$(FAKETIME) FAKETIME_NO_CACHE=1 \
		FAKETIME_TIMESTAMP_FILE=$(CURDIR)/$(TESTBIN)/faketime.txt mono $(RUNNER) $(TESTBIN)/Project1.Tests.dll -noshadow

.PHONY: run test
